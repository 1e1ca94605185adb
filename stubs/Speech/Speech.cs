// Stands in for System.Speech (speech recognition and synthesis of the .NET Framework), which Mono
// does not have. It behaves as a machine with no speech recognizer installed: grammars can be
// built and loaded, but starting recognition throws InvalidOperationException as the framework
// does there; the synthesizer has no audio device, so speaking returns at once. Only the members
// the client's voice commands (CAIRS.VoiceCommand.VoiceCommandUtility) call are here.
using System;
using System.Collections.Generic;

namespace System.Speech.Recognition
{
    public enum RecognizeMode
    {
        Single = 0,
        Multiple = 1,
    }

    /// <summary>A set of alternative phrases.</summary>
    public class Choices
    {
        private readonly List<string> m_phrases = new List<string>();

        public Choices() { }

        public Choices(params string[] phrases) { Add(phrases); }

        public void Add(params string[] phrases)
        {
            if (phrases != null) m_phrases.AddRange(phrases);
        }

        internal IList<string> Phrases { get { return m_phrases; } }
    }

    /// <summary>The phrases (and free dictation after them) a grammar accepts.</summary>
    public class GrammarBuilder
    {
        private readonly List<string> m_parts = new List<string>();

        public GrammarBuilder() { }

        public GrammarBuilder(string phrase) { Append(phrase); }

        public GrammarBuilder(Choices alternateChoices)
        {
            if (alternateChoices != null) m_parts.Add("(" + string.Join("|", alternateChoices.Phrases) + ")");
        }

        public void Append(string phrase)
        {
            if (!string.IsNullOrEmpty(phrase)) m_parts.Add(phrase);
        }

        /// <summary>Any spoken text may follow.</summary>
        public void AppendDictation() { m_parts.Add("*"); }

        public override string ToString() { return string.Join(" ", m_parts); }
    }

    public class Grammar
    {
        public Grammar(GrammarBuilder builder)
        {
            if (builder == null) throw new ArgumentNullException(nameof(builder));
            Name = builder.ToString();
        }

        public string Name { get; set; }

        public bool Enabled { get; set; } = true;
    }

    public class RecognitionResult
    {
        internal RecognitionResult(string text) { Text = text; }

        public string Text { get; private set; }
    }

    public class SpeechRecognizedEventArgs : EventArgs
    {
        internal SpeechRecognizedEventArgs(RecognitionResult result) { Result = result; }

        public RecognitionResult Result { get; private set; }
    }

    /// <summary>
    /// The in-process recognizer. Grammars are kept; no recognizer is installed, so starting
    /// recognition throws and SpeechRecognized is never raised.
    /// </summary>
    public class SpeechRecognitionEngine : IDisposable
    {
        private const string NoRecognizer = "No recognizer is installed.";
        private readonly List<Grammar> m_grammars = new List<Grammar>();

        public event EventHandler<SpeechRecognizedEventArgs> SpeechRecognized;

        public ICollection<Grammar> Grammars { get { return m_grammars.AsReadOnly(); } }

        public void LoadGrammar(Grammar grammar)
        {
            if (grammar == null) throw new ArgumentNullException(nameof(grammar));
            m_grammars.Add(grammar);
        }

        public void UnloadAllGrammars() { m_grammars.Clear(); }

        public void SetInputToDefaultAudioDevice() { }

        public void RecognizeAsync(RecognizeMode mode)
        {
            throw new InvalidOperationException(NoRecognizer);
        }

        public void RecognizeAsyncCancel() { }

        public void RecognizeAsyncStop() { }

        public void Dispose()
        {
            m_grammars.Clear();
            SpeechRecognized = null;
        }
    }
}

namespace System.Speech.Synthesis
{
    public class Prompt
    {
        internal Prompt(string text) { Text = text; }

        public string Text { get; private set; }

        public bool IsCompleted { get { return true; } }
    }

    /// <summary>The speech synthesizer: there is no audio device, so speaking completes at once.</summary>
    public class SpeechSynthesizer : IDisposable
    {
        public void SetOutputToDefaultAudioDevice() { }

        public void SetOutputToNull() { }

        public Prompt SpeakAsync(string textToSpeak) { return new Prompt(textToSpeak); }

        public void Speak(string textToSpeak) { }

        public void Dispose() { }
    }
}
