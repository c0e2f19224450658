/*
 * Two COM-visible batch action codes, 1 and 2. An unset value of 0 matches neither.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EDCBatchActionEnum
    /// </summary>
    [Guid("609B7C0D-6282-4B02-8B05-A01383559133")]
    public enum EDCBatchActionEnum
    {
        aBatchSummary = 1,
        aBatchClose = 2,
    }
}
