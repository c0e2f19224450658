/*
 * Eight COM-visible gift action codes, 1 to 8. Each void follows the action it reverses, as gSale
 * is 2 and gVoidSale is 3.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum GiftActionEnum
    /// </summary>
    [Guid("E5A63525-08C3-4D8C-8ACF-516609E56C3D")]
    public enum GiftActionEnum
    {
        gIssue = 1,
        gSale = 2,
        gVoidSale = 3,
        gReturn = 4,
        gVoidReturn = 5,
        gReload = 6,
        gVoidReload = 7,
        gBalance = 8,
    }
}
