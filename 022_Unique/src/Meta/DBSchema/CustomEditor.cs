/*
 * Translates field values between their stored form and what a client sees, using an editor chosen
 * by a string key. A plain CustomEditor with an empty key passes values through unchanged. With a
 * key, it builds the matching subclass through GetEditor on first use, caches it, and hands each
 * call to it. The only key GetEditor recognises is JsonPassword's, whose editor stores an entered
 * password as JSON holding encrypted text, a salt and a source label, and sends a fixed mask back
 * to the client in place of the stored value.
 */
using System;
using Unique.Utilities;
using Unique.Meta.Setting;

namespace Unique.Meta.DBSchema
{
    [Serializable]
    public class CustomEditor
    {
        public CustomEditor()
        { }

        public CustomEditor(string p_editorKey)
        {
            this.EditorKey = p_editorKey;
        }

        /// <summary>
        /// Filled once by ResolveEditor and reused afterwards; a later change to EditorKey does not
        /// rebuild it.
        /// </summary>
        private CustomEditor m_internalEditor;

        public virtual object TranslateValueFromClient(object newValue)
        {
            if(IsDefaultEditor()) return newValue;

            var editor = ResolveEditor();
            return editor.TranslateValueFromClient(newValue);
        }

        public virtual object TranslateValueToClient(object rawValue)
        {
            if (IsDefaultEditor()) return rawValue;
            
            var editor = ResolveEditor();
            return editor.TranslateValueToClient(rawValue);
        }

        public string EditorKey { get; set; }

        public virtual bool ShouldHideText()
        {
            if (IsDefaultEditor()) return false;

            var editor = ResolveEditor();
            return editor.ShouldHideText();
        }

        private bool IsDefaultEditor()
        {
            return string.IsNullOrEmpty(EditorKey);
        }

        private CustomEditor ResolveEditor()
        {
            if (IsDefaultEditor()) return this;

            // A subclass whose key equals its own DefaultKey is already the concrete editor, so it
            // resolves to itself.
            if (EditorKey == this.DefaultKey()) return this;

            if (m_internalEditor == null)
            {
                // An unknown key throws inside GetEditor because allowDefault is false. The check
                // after it compares the built editor's key with that editor's own DefaultKey; for
                // JsonPassword, the constructor and DefaultKey both use JsonPassword.Key.
                m_internalEditor = GetEditor(EditorKey, false);
                if (m_internalEditor.EditorKey != m_internalEditor.DefaultKey())
                {
                    throw new ApplicationException("Invalid custom editor.  Editor Key does not match.");
                }
            }

            return m_internalEditor;
        }

        public virtual string DefaultKey()
        {
            return string.Empty;
        }

        /// <summary>
        /// Builds a fresh instance on each call. A null, empty or unknown key matches the default
        /// branch: it throws when allowDefault is false, and otherwise returns a pass-through base
        /// editor with an empty key.
        /// </summary>
        public static CustomEditor GetEditor(string key, bool allowDefault)
        {
            switch (key)
            {
                case CustomEditor.JsonPassword.Key:
                    return new JsonPassword();

                default:
                    if (!allowDefault)
                    {
                        throw new ApplicationException("No editor defined for key, " + key);
                    }
                    break;
            }
            return new CustomEditor();
        }

        [Serializable]
        public class JsonPassword : CustomEditor
        {
            /// <summary>
            /// Used both as the EditorKey that GetEditor switches on and as DefaultKey, so the two
            /// must stay equal or ResolveEditor throws.
            /// </summary>
            public const string Key = "JsonPassword";

            public JsonPassword()
                : base(JsonPassword.Key)
            { }

            public override string DefaultKey()
            {
                return CustomEditor.JsonPassword.Key;
            }

            public override object TranslateValueFromClient(object newValue)
            {
                string rawPassword = newValue != null ? newValue.ToString() : null;
                // A null or blank entry is returned unchanged, so nothing is encrypted for it.
                if (string.IsNullOrEmpty(rawPassword))
                {
                    return newValue;
                }

                // The stored value is the JSON text of the Data object, not the password itself.
                Data jsonData = Data.SetForCairs(rawPassword);
                return jsonData.SerializeJson();
            }

            public override object TranslateValueToClient(object rawValue)
            {
                // The stored JSON is never sent back. An empty value maps to an empty string and
                // anything else maps to the mask, so the client can still tell a set value from an
                // unset one.
                if (string.IsNullOrEmpty(rawValue != null ? rawValue.ToString() : null))
                {
                    return string.Empty;
                }

                return "********";
            }

            public Data TranslateDirect(string value)
            {
                // A null or empty stored value yields a Data whose properties are all null.
                if (string.IsNullOrEmpty(value)) return new Data();
                return Newtonsoft.Json.JsonConvert.DeserializeObject<Data>(value);
            }

            public override bool ShouldHideText()
            {
                return true;
            }

            public class Data
            {
                public static Data SetForSource(string encPassword, string sourceName, string algorithm, string saltValue = "")
                {
                    Data jsonData = new Data();
                    jsonData.EncryptedData = encPassword;
                    jsonData.Algoritm = algorithm;
                    jsonData.SaltValue = saltValue;
                    jsonData.Source = sourceName;

                    return jsonData;
                }

                public static Data SetFromSwitch(string switchEncPassword, string switchAlgorithm)
                {
                    return SetForSource(switchEncPassword, "3C", switchAlgorithm, string.Empty);
                }

                public static Data SetForCairs(string rawPassword)
                {
                    // The salt is kept in the Data next to the encrypted text so GetCairsRawText
                    // can hand it back to DecryptText; the algorithm string is only a recorded
                    // label here.
                    string saltValue = System.Guid.NewGuid().ToString();

                    Encrypt eng = new Encrypt();
                    Data jsonData = SetForSource(eng.EncryptText(rawPassword, saltValue), Data.mc_cairsSource, "3DES", saltValue);

                    return jsonData;
                }

                private const string mc_cairsSource = "cairs";

                /// <summary>
                /// Newtonsoft writes and reads these property names as the JSON keys, so renaming
                /// one, including the spelling Algoritm, stops values that are already stored from
                /// filling it.
                /// </summary>
                public string Algoritm { get; set; }
                public string Source { get; set; }
                public string SaltValue { get; set; }
                public string EncryptedData { get; set; }


                public bool IsFromCairs()
                {
                    return this.Source == mc_cairsSource;
                }

                public string ResolveDirectPassword()
                {
                    // Values this code encrypted give a placeholder text instead of being
                    // decrypted; values from other sources return EncryptedData as stored.
                    if (this.IsFromCairs())
                    {
                        return "(pending)";
                    }
                    else
                    {
                        return this.EncryptedData;
                    }
                }

                public string GetCairsRawText()
                {
                    Encrypt eng = new Encrypt();
                    return eng.DecryptText(EncryptedData, SaltValue);
                }

                public string SerializeJson()
                {
                    return Newtonsoft.Json.JsonConvert.SerializeObject(this);
                }
            }


        }
    }
}
