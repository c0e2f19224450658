/*
 * Nine COM-visible credit action codes, 1 to 9, with the void actions at 6 to 8. Casting an int
 * outside 1 to 9 gives an unnamed value, not an error.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EDCCreditActionEnum
    /// </summary>
    [Guid("315CF6E9-819F-4FE7-95D8-078A302F03C9")]
    public enum EDCCreditActionEnum
    {
        aSale = 1,
        aVoiceCapture = 2,
        aPreAuth = 3,
        aPreAuthCapture = 4,
        aReturn = 5,
        aVoidSale = 6,
        aVoidPreAuthCapture = 7,
        aVoidReturn = 8,
        aAdjustGratuity = 9,
    }
}
