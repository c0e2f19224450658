/*
 * Three COM-visible pay scale codes, 1 to 3, running from RegularTime to DoubleTime.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EHolidayPayScale
    /// </summary>
    [Guid("35C38E9D-B15B-4D1D-B018-1C6CDC23AA46")]
    public enum EHolidayPayScale
    {
        RegularTime = 1,
        OverTime = 2,
        DoubleTime = 3,
    }
}
