/*
 * Three COM-visible result codes: approval is 1, declined is 2 and error is 3. A value of 0 is
 * unnamed.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EDCResultEnum
    /// </summary>
    [Guid("4E98EF7D-F2DB-47C3-8CE4-5E5334EBD5B0")]
    public enum EDCResultEnum
    {
        rApproval = 1,
        rDeclined = 2,
        rError = 3,
    }
}
