namespace Unique.Framework.Customization.Model
{
    /// <summary>
    /// Whom a display customization is saved for: the current user, a profile, or the whole
    /// system. Shown by its caption.
    /// </summary>
    public class Scope
    {
        private Scope(string caption)
        {
            this.Caption = caption;
        }

        public string Caption { get; private set; }

        public static Scope ForMyself()
        {
            return new Scope("Myself");
        }

        public static Scope ForProfile()
        {
            return new Scope("Profile");
        }

        public static Scope ForSystem()
        {
            return new Scope("System");
        }

        public override string ToString()
        {
            return this.Caption;
        }
    }
}
