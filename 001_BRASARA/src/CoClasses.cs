using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
  /// <summary>
  /// Coclass-backed interfaces of the type library, after the pattern of COrderEntry in
  /// COrderEntryClass.cs: each one carries the Guid of its _X interface, and CoClass where an XClass exists.
  /// </summary>
  [ComImport, CoClass(typeof(COrderHeaderClass)), TypeLibType(4162), Guid("9DAE1DC8-FDA3-4E39-B6A8-88B37DB85C48")]
  public interface COrderHeader : _COrderHeader
  {
  }

  [ComImport, CoClass(typeof(COrderTransactionClass)), TypeLibType(4162), Guid("BB9792D9-52AD-4C81-A87A-50CD94F99886")]
  public interface COrderTransaction : _COrderTransaction
  {
  }

  [ComImport, CoClass(typeof(CPaymentReceivedClass)), TypeLibType(4162), Guid("CDF71EB0-F1E9-4295-8B20-26CA455102E0")]
  public interface CPaymentReceived : _CPaymentReceived
  {
  }

  [ComImport, CoClass(typeof(CPaymentsReceivedClass)), TypeLibType(4162), Guid("2C168930-6984-4BCC-97D7-F3F28769F41F")]
  public interface CPaymentsReceived : _CPaymentsReceived
  {
  }

  [ComImport, CoClass(typeof(CSettleOrderClass)), TypeLibType(4162), Guid("9A643934-0EA3-4547-86FA-8D8FF759E2CB")]
  public interface CSettleOrder : _CSettleOrder
  {
  }

  [ComImport, CoClass(typeof(CSystemInfoClass)), TypeLibType(4162), Guid("FA5BA3C8-FCC8-4B16-AB7D-7619ABDA57A8")]
  public interface CSystemInfo : _CSystemInfo
  {
  }

  [ComImport, CoClass(typeof(CMenuItemClass)), TypeLibType(4162), Guid("716FF129-2C38-4903-A61C-31BD57A5FF97")]
  public interface CMenuItem : _CMenuItem
  {
  }

  [ComImport, TypeLibType(4162), Guid("8051E443-A8B9-43CD-BD89-34967A83DD86")]
  public interface CEmployeeFile : _CEmployeeFile
  {
  }

  [ComImport, CoClass(typeof(CGiftCardParserClass)), TypeLibType(4162), Guid("F74F0E15-7D6D-40E5-8780-4F8EC2902DDD")]
  public interface CGiftCardParser : _CGiftCardParser
  {
  }

  [ComImport, CoClass(typeof(CGiftResponseClass)), TypeLibType(4162), Guid("33B42561-0536-43BD-A75B-AD97220E909E")]
  public interface CGiftResponse : _CGiftResponse
  {
  }

  [ComImport, CoClass(typeof(CWSWorldGiftClass)), TypeLibType(4162), Guid("5A2FBD6D-2C96-4F37-B63C-74DDF8D32017")]
  public interface CWSWorldGift : _CWSWorldGift
  {
  }

  /// <summary>
  /// Collection interfaces that the type library names; no member of them is used here.
  /// </summary>
  public interface COrderTransactions
  {
  }

  public interface CListItems
  {
  }

  public interface CDataTableEx
  {
  }

  /// <summary>
  /// Event plumbing for __CAFID_EventProvider in __CAFID_EventProvider.cs: the provider adds and
  /// removes handlers, and each handler gets a sink that the connection point calls back.
  /// </summary>
  public delegate void __CAFID_AccessCodeAcquiredEventHandler(string accessCode);

  [ComVisible(false)]
  public interface __CAFID_Event
  {
    void add_AccessCodeAcquired(__CAFID_AccessCodeAcquiredEventHandler handler);
    void remove_AccessCodeAcquired(__CAFID_AccessCodeAcquiredEventHandler handler);
  }

  [ClassInterface(ClassInterfaceType.None)]
  internal sealed class __CAFID_SinkHelper
  {
    public int m_dwCookie;
    public __CAFID_AccessCodeAcquiredEventHandler m_AccessCodeAcquiredDelegate;

    public void AccessCodeAcquired(string accessCode)
    {
      if (m_AccessCodeAcquiredDelegate != null)
        m_AccessCodeAcquiredDelegate(accessCode);
    }
  }
}
