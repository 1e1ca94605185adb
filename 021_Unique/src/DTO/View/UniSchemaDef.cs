namespace Unique.DTO.View
{
    /// <summary>
    /// The views' column names reached by view name. Each nested class is the SchemaDef of the view
    /// of the same name, so the constants are held once, in that view's SchemaDef.
    /// </summary>
    public static class UniSchemaDef
    {
        public class SubscriberBillingAuthCodeView : Unique.DTO.View.SubscriberBillingAuthCodeView.SchemaDef { }
        public class SubscriberMainView : Unique.DTO.View.SubscriberMainView.SchemaDef { }
        public class SubscriberManagerAssocList : Unique.DTO.View.SubscriberManagerAssocList.SchemaDef { }
    }
}
