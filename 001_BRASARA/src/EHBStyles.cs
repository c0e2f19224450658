/*
 * Four COM-visible style codes, 1 to 4: two horizontal and two vertical placements.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EHBStyles
    /// </summary>
    [Guid("5101650C-12B0-4318-9F50-0C879A132EF1")]
    public enum EHBStyles
    {
        HBHorzLeft = 1,
        HBHorzRight = 2,
        HBVertTop = 3,
        HBVertBottom = 4,
    }
}
