/*
 * Nine COM-visible adjustment reason codes, 1 to 9. The member variance is spelled in lower case,
 * so references must match that exactly.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EInvAdjReason
    /// </summary>
    [Guid("7C95FCD0-2B6C-4BF8-9822-988137140FC3")]
    public enum EInvAdjReason
    {
        TransferIn = 1,
        NonPOPurchase = 2,
        TransferOut = 3,
        Waste = 4,
        Lost = 5,
        Theft = 6,
        Spoilage = 7,
        variance = 8,
        Returned = 9,
    }
}
