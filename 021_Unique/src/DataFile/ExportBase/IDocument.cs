/*
 * A document that can be written out to a file path or to a stream.
 */
using System.IO;

namespace Unique.DataFile.ExportBase
{
    public interface IDocument
    {
        void Save(string filePath);
        void Save(Stream outputStream);
    }
}
