/*
 * Twenty-four COM-visible payment codes, contiguous from 1 to 24. This is the type of the
 * lPaymentType argument of SettlementReceivePayment in _CAPIMethods. The value reaches the COM
 * component as a plain integer, so the explicit numbers must stay as written, or a payment sent as
 * ptCreditCardCash would no longer arrive as 24.
 */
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
        PAID_BY_FREE = 14,
        PAID_BY_CREDIT = 15,
        PAID_BY_PRIVELEGE_CARD = 16,
        PAID_BY_GOODWILL = 17,
        ptPOSCreditCard = 18,
        ptPOSCreditCardCash = 19,
        ptPOSCreditCardCheck = 20,
        ptOnlyPOSCreditCardCheck = 21,
        ptOnlyPOSCreditCard = 22,
        ptOnlyCreditCard = 23,
        ptCreditCardCash = 24,
    }
}
