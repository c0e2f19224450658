using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EPaymentTypes
    /// </summary>
    [Guid("A2FE27B8-6BAB-4176-8BD3-F00AE8A17EC9")]
    public enum EPaymentTypes
    {
        /// <summary>
        /// These values are passed to SettlementReceivePayment as they are, so existing numbers
        /// must stay unchanged.
        /// </summary>
        Cash = 1,
        Check = 2,
        Visa = 3,
        Mastercard = 4,
        AmericanExpress = 5,
        Novus = 6,
        CarteBlanche = 7,
        DinersClub = 8,
        ATM = 9,
        HouseAccount = 10,
        GiftCertificate = 11,
        Complimentary = 12,
        PMSRoomCharge = 13,
    }
}
