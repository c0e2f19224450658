/*
 * Ten COM-visible AVS result codes, numbered 1 to 10. The explicit values are what crosses the
 * interop boundary, so renumbering changes what the component and its callers agree on.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EDCAVSResponseEnum
    /// </summary>
    [Guid("5E32B534-719D-48BF-8265-C7BCC6DFE6A0")]
    public enum EDCAVSResponseEnum
    {
        aNoMatch = 1,
        aMatch = 2,
        aAddressMatchOnly = 3,
        aZipCodeMatchOnly = 4,
        aAVSFormatIncorrect = 5,
        aAVSInfoNotAvail = 6,
        aAVSNotSupportedInTrans = 7,
        aAVSNotSupportedByCard = 8,
        aAVSNotSupportedByIssuer = 9,
        aNoResponseFromIssuer = 10,
    }
}
