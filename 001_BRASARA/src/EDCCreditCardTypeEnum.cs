/*
 * Ten COM-visible card type codes, 1 to 10. tUnknown is 9 and tOther is 10, so a test for one does
 * not cover the other.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EDCCreditCardTypeEnum
    /// </summary>
    [Guid("8A6C5BF7-AD8E-439F-9D44-DB8622B10AAC")]
    public enum EDCCreditCardTypeEnum
    {
        tMastercard = 1,
        tVisa = 2,
        tAmericanExpress = 3,
        tDiscover = 4,
        tCarteBlanche = 5,
        tDinersClub = 6,
        tEnroute = 7,
        tJCB = 8,
        tUnknown = 9,
        tOther = 10,
    }
}
