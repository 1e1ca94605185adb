// Stand-in for the metadata import service process (moves imported metadata between the metadata
// tables). No part holds the engine; this class does no work.
using Unique.Utilities;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// Stand-in: the metadata import manager is not part of this build.
    /// </summary>
    public class MoveMetadataCESProcess
    {
        /// <summary>
        /// Sets the model state's exception to say that the metadata import manager is not part of this build.
        /// </summary>
        public static void MoveMetadataBetweenTables(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The metadata import manager is not part of this build.");
        }
    }
}
