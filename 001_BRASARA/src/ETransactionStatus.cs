/*
 * Two COM-visible item states: ActiveItem is 1 and VoidedItem is 2. A value of 0 is unnamed.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum ETransactionStatus
    /// </summary>
    [Guid("5B9F943E-9C2A-45A2-B38D-A89F829AD0AD")]
    public enum ETransactionStatus
    {
        ActiveItem = 1,
        VoidedItem = 2,
    }
}
