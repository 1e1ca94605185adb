/*
 * An error message plus JSON data, the shape of ActionModel.APIException.
 */
namespace Unique.CAIRS.API.ModelBase
{
   public class ExceptionModel
    {
        public string Message { get; set; }

        public string JsonData { get; set; }
    }
}
