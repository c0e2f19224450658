/*
 * Eight COM-visible transaction type codes, 1 to 8. TBATCH, written in capitals, is value 8 in the
 * same list as the tender types.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EDCTransactionTypeEnum
    /// </summary>
    [Guid("BEEB12F1-124E-48B5-9E13-FECF76520FA4")]
    public enum EDCTransactionTypeEnum
    {
        tCredit = 1,
        tDebitUS = 2,
        tDebitCanada = 3,
        tEBT = 4,
        tGift = 5,
        tCheck = 6,
        tLoyalty = 7,
        TBATCH = 8,
    }
}
