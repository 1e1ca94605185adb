/*
 * Takes a header built from a field schema and rows of untyped data for a document.
 */
using System.Collections;
using System.Collections.Generic;

namespace Unique.DataFile.ExportBase
{
    public interface IDocumentData
    {
        void AddHeader(IEnumerable<Field> schema);
        void AddData(IEnumerable data);
    }
}
