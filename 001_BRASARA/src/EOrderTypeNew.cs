/*
 * Six COM-visible order type codes, 1 to 6, with NBarTab inserted at 5. Casting EOrderType.CStore
 * (5) to this type therefore gives NBarTab, not NCStore.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EOrderTypeNew
    /// </summary>
    [Guid("49A279E2-CDC9-45CA-B67A-23C480983918")]
    public enum EOrderTypeNew
    {
        NDineIn = 1,
        NTakeOut = 2,
        NDriveThru = 3,
        NDelivery = 4,
        NBarTab = 5,
        NCStore = 6,
    }
}
