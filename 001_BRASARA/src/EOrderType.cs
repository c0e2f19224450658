/*
 * Five COM-visible order type codes, 1 to 5. CStore is 5 here, but NCStore is 6 in EOrderTypeNew.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EOrderType
    /// </summary>
    [Guid("7D6F3546-F427-48F5-BE78-6195F5715632")]
    public enum EOrderType
    {
        DineIn = 1,
        TakeOut = 2,
        DriveThru = 3,
        Delivery = 4,
        CStore = 5,
    }
}
