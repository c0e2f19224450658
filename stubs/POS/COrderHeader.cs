// Stand-in for the POS program's order header (ProgId BRASARA.COrderHeader) and order
// transaction (ProgId BRASARA.COrderTransaction) objects.
using System;
using System.Data;
using System.Runtime.InteropServices;
using Mono.Data.Sqlite;

namespace PosStandIn
{
    [ProgId("BRASARA.COrderHeader")]
    public class COrderHeader
    {
        internal int OrderId;

        /// <summary>
        /// From the stored order: quantity times price (a price of -1 is the item's default unit
        /// price), plus add-on prices and charges, less discounts.
        /// </summary>
        public decimal AmountDue
        {
            get
            {
                using (SqliteConnection connection = PosDatabase.Open())
                {
                    DataTable amount = PosDatabase.Query(connection,
                        "SELECT (SELECT IFNULL(SUM(T.Quantity * (CASE WHEN T.UnitPrice = -1 THEN MI.DEFAULTUNITPRICE ELSE T.UnitPrice END)), 0) FROM OrderTransactions T INNER JOIN MENUITEMS MI ON MI.MENUITEMID = T.MenuItemID WHERE T.OrderID = H.OrderID)"
                        + " + (SELECT IFNULL(SUM(T.Quantity * M.ModifierAmount), 0) FROM OrderTransactionModifiers M INNER JOIN OrderTransactions T ON T.OrderID = M.OrderID AND T.TransactionIndex = M.TransactionIndex WHERE M.OrderID = H.OrderID)"
                        + " + H.ServiceCharge + H.Surcharge + H.CashGratuity - H.CashDiscount FROM OrderHeaders H WHERE H.OrderID = @p0", OrderId);
                    return amount.Rows.Count == 0 ? 0 : Math.Round(Convert.ToDecimal(amount.Rows[0][0]), 2);
                }
            }
        }
    }

    [ProgId("BRASARA.COrderTransaction")]
    public class COrderTransaction
    {
    }
}
