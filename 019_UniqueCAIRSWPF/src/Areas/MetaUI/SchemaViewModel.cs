/*
 * Wraps a DTOBasic metadata object, passed to its constructor, in a private field.
 */
using Unique.DTO.Table.SystemMetadataMain;

namespace Unique.CAIRS.WPF.Areas.MetaUI
{
    public class SchemaViewModel 
    {
      
      
         DTOBasic Data;


       

        public SchemaViewModel(DTOBasic dtoMeta)
        
        {
            Data = dtoMeta;
             
        }
 



    }
}
