/*
 * Exposes only a required StartDate.
 */
using System;

namespace Unique.DTO.Table
{
    public interface IProcessMain
    {
        DateTime StartDate { get; set; }
    }
}
