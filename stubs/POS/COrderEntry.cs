// Stand-in for the POS program's order entry object (ProgId BRASARA.COrderEntry): builds an order
// in memory, saves it into the stand-in's order tables, recalls it by id and prints its receipts
// as text files.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using Mono.Data.Sqlite;

namespace PosStandIn
{
    [ProgId("BRASARA.COrderEntry")]
    public class COrderEntry
    {
        private class Transaction
        {
            public int MenuItemId;
            public double Quantity;
            public double UnitPrice;
            public string ShortNote = "";
            public List<KeyValuePair<int, double>> Modifiers = new List<KeyValuePair<int, double>>();
        }

        private int orderId;
        private int orderType;
        private int employeeId;
        private int customerId;
        private string customerName = "";
        private int orderStatus;
        private string orderDateTime = "";
        private string holdOrderInfo = "";
        private double serviceCharge;
        private double surcharge;
        private double cashGratuity;
        private double cashDiscount;
        private List<Transaction> transactions = new List<Transaction>();

        private static double Number(object value)
        {
            return string.IsNullOrEmpty(Convert.ToString(value, CultureInfo.InvariantCulture)) ? 0 : Convert.ToDouble(value, CultureInfo.InvariantCulture);
        }

        public void NewOrder(object eOrderType, int lEmployeeID, bool bUseSecLang, int lDineInTableID, object lCustomerID,
            object serviceChargeAmount, object surchargeAmount, string szGuestName, string szNote)
        {
            orderId = 0;
            orderType = Convert.ToInt32(eOrderType);
            employeeId = lEmployeeID;
            customerId = Convert.ToInt32(lCustomerID);
            serviceCharge = Number(serviceChargeAmount);
            surcharge = Number(surchargeAmount);
            customerName = ""; orderStatus = 0; orderDateTime = ""; holdOrderInfo = "";
            cashGratuity = 0; cashDiscount = 0;
            transactions = new List<Transaction>();
        }

        public void SetCashGratuity(object amount) { cashGratuity = Number(amount); }
        public void SetSpecificCustomerName(string name) { customerName = name; }
        public void SetCustomerID(object lCustomerID) { customerId = Convert.ToInt32(lCustomerID); }
        public void SetOrderStatus(object eStatus) { orderStatus = Convert.ToInt32(eStatus); }
        public void SetOrderDateTime(string dateTime) { orderDateTime = dateTime; }
        public void SetHoldOrderInfo(string dateTime) { holdOrderInfo = dateTime; }
        public void UpdateGuestReceipt() { }

        /// <summary>
        /// Adds the item as a new transaction; false when the POS has no such item.
        /// </summary>
        public bool MenuItemIncrement(object lMenuItemID, int lModifierID, bool bOpenItem, object quantity, bool bAutoPopup,
            string szOpenItemText, int lSeat, object price, object outTransaction)
        {
            int itemId = Convert.ToInt32(lMenuItemID);
            using (SqliteConnection connection = PosDatabase.Open())
                if (PosDatabase.Query(connection, "SELECT MENUITEMID FROM MENUITEMS WHERE MENUITEMID = @p0", itemId).Rows.Count == 0)
                    return false;
            transactions.Add(new Transaction { MenuItemId = itemId, Quantity = Number(quantity), UnitPrice = Number(price) });
            return true;
        }

        /// <summary>
        /// Transactions are numbered from 1.
        /// </summary>
        public int GetLastTransactionIndex() { return transactions.Count; }

        public void SetShortNote(int index, string note) { transactions[index - 1].ShortNote = note; }

        public void AddModifierToTransaction(int index, int lMenuModifierID, string amount, bool bDefault)
        {
            transactions[index - 1].Modifiers.Add(new KeyValuePair<int, double>(lMenuModifierID, Number(amount)));
        }

        /// <summary>
        /// Each call adds to the order's cash discount, so a discount and a coupon both count.
        /// </summary>
        public void SetCashDiscountAmount(decimal amount, int lEmployeeID) { cashDiscount += (double)amount; }

        /// <summary>
        /// Stores the order, as a new one or over its earlier copy, and keeps its id; false, with
        /// nothing stored, when the database refuses it.
        /// </summary>
        public bool SaveOrder(object bPrint, bool bDisplayPayment)
        {
            int previousId = orderId;
            try
            {
                using (SqliteConnection connection = PosDatabase.Open())
                using (SqliteTransaction sqlTransaction = connection.BeginTransaction())
                {
                    object[] header = { orderType, employeeId, customerId, customerName, orderStatus, orderDateTime, holdOrderInfo,
                        serviceCharge, surcharge, cashGratuity, cashDiscount, orderId };
                    if (orderId == 0)
                    {
                        PosDatabase.Execute(connection, "INSERT INTO OrderHeaders (OrderType, EmployeeID, CustomerID, SpecificCustomerName, OrderStatus, OrderDateTime, HoldOrderInfo, ServiceCharge, Surcharge, CashGratuity, CashDiscount) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)", header);
                        orderId = Convert.ToInt32(PosDatabase.Query(connection, "SELECT last_insert_rowid()").Rows[0][0]);
                    }
                    else
                    {
                        PosDatabase.Execute(connection, "UPDATE OrderHeaders SET OrderType = @p0, EmployeeID = @p1, CustomerID = @p2, SpecificCustomerName = @p3, OrderStatus = @p4, OrderDateTime = @p5, HoldOrderInfo = @p6, ServiceCharge = @p7, Surcharge = @p8, CashGratuity = @p9, CashDiscount = @p10 WHERE OrderID = @p11", header);
                        PosDatabase.Execute(connection, "DELETE FROM OrderTransactions WHERE OrderID = @p0", orderId);
                        PosDatabase.Execute(connection, "DELETE FROM OrderTransactionModifiers WHERE OrderID = @p0", orderId);
                    }
                    for (int i = 0; i < transactions.Count; i++)
                    {
                        Transaction t = transactions[i];
                        PosDatabase.Execute(connection, "INSERT INTO OrderTransactions (OrderID, TransactionIndex, MenuItemID, Quantity, UnitPrice, ShortNote) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                            orderId, i + 1, t.MenuItemId, t.Quantity, t.UnitPrice, t.ShortNote);
                        foreach (KeyValuePair<int, double> modifier in t.Modifiers)
                            PosDatabase.Execute(connection, "INSERT INTO OrderTransactionModifiers (OrderID, TransactionIndex, MenuModifierID, ModifierAmount) VALUES (@p0, @p1, @p2, @p3)",
                                orderId, i + 1, modifier.Key, modifier.Value);
                    }
                    sqlTransaction.Commit();
                }
            }
            catch (SqliteException)
            {
                orderId = previousId;
                return false;
            }
            return true;
        }

        public int GetOrderID() { return orderId; }

        /// <summary>
        /// Loads a stored order by its id; false when there is none.
        /// </summary>
        public bool RecallOrder(object lOrderID, bool bReadOnly, bool bSilent, bool bLock)
        {
            using (SqliteConnection connection = PosDatabase.Open())
            {
                DataTable header = PosDatabase.Query(connection, "SELECT * FROM OrderHeaders WHERE OrderID = @p0", Convert.ToInt32(lOrderID));
                if (header.Rows.Count == 0)
                    return false;
                DataRow h = header.Rows[0];
                orderId = Convert.ToInt32(h["OrderID"]); orderType = Convert.ToInt32(h["OrderType"]); employeeId = Convert.ToInt32(h["EmployeeID"]);
                customerId = Convert.ToInt32(h["CustomerID"]); customerName = Convert.ToString(h["SpecificCustomerName"]);
                orderStatus = Convert.ToInt32(h["OrderStatus"]); orderDateTime = Convert.ToString(h["OrderDateTime"]);
                holdOrderInfo = Convert.ToString(h["HoldOrderInfo"]); serviceCharge = Number(h["ServiceCharge"]);
                surcharge = Number(h["Surcharge"]); cashGratuity = Number(h["CashGratuity"]); cashDiscount = Number(h["CashDiscount"]);
                transactions = new List<Transaction>();
                foreach (DataRow t in PosDatabase.Query(connection, "SELECT * FROM OrderTransactions WHERE OrderID = @p0 ORDER BY TransactionIndex", orderId).Rows)
                    transactions.Add(new Transaction { MenuItemId = Convert.ToInt32(t["MenuItemID"]), Quantity = Number(t["Quantity"]), UnitPrice = Number(t["UnitPrice"]), ShortNote = Convert.ToString(t["ShortNote"]) });
                foreach (DataRow m in PosDatabase.Query(connection, "SELECT * FROM OrderTransactionModifiers WHERE OrderID = @p0", orderId).Rows)
                    transactions[Convert.ToInt32(m["TransactionIndex"]) - 1].Modifiers.Add(new KeyValuePair<int, double>(Convert.ToInt32(m["MenuModifierID"]), Number(m["ModifierAmount"])));
            }
            return true;
        }

        public COrderHeader GetOrderHeader() { return new COrderHeader { OrderId = orderId }; }

        public void PrintGuestReceipt(bool bPrintPrice, bool bReprint, int lCopies) { Print("Guest", false); }
        public void PrintPackagerReceipt() { Print("Packager", false); }
        public void PrintKitchenReceipt(object chainedOrders, int lLocale, bool bAll) { Print("Kitchen", false); }
        public void PrintPizzaLabels(bool bAll) { Print("PizzaLabels", true); }

        /// <summary>
        /// Writes the stored order as a text receipt into the printer folder; pizza labels list
        /// the pizza items only.
        /// </summary>
        private void Print(string receipt, bool pizzaOnly)
        {
            StringBuilder text = new StringBuilder();
            text.AppendLine(receipt + " receipt, order " + orderId + ", " + customerName);
            using (SqliteConnection connection = PosDatabase.Open())
            {
                foreach (DataRow t in PosDatabase.Query(connection, "SELECT T.TransactionIndex AS TransactionIndex, T.Quantity AS Quantity, MI.MENUITEMTEXT AS ItemText, T.ShortNote AS ShortNote FROM OrderTransactions T INNER JOIN MENUITEMS MI ON MI.MENUITEMID = T.MenuItemID WHERE T.OrderID = @p0 AND (@p1 = 0 OR MI.PIZZA <> 0) ORDER BY T.TransactionIndex", orderId, pizzaOnly ? 1 : 0).Rows)
                {
                    text.AppendLine(t["Quantity"] + " x " + t["ItemText"] + (Convert.ToString(t["ShortNote"]) == "" ? "" : " (" + t["ShortNote"] + ")"));
                    foreach (DataRow m in PosDatabase.Query(connection, "SELECT MM.MENUMODIFIERTEXT AS ModifierText FROM OrderTransactionModifiers M INNER JOIN MENUMODIFIERS MM ON MM.MENUMODIFIERID = M.MenuModifierID WHERE M.OrderID = @p0 AND M.TransactionIndex = @p1", orderId, t["TransactionIndex"]).Rows)
                        text.AppendLine("    " + m["ModifierText"]);
                }
            }
            text.AppendLine("Amount due: " + GetOrderHeader().AmountDue.ToString(CultureInfo.InvariantCulture));
            string folder = Environment.GetEnvironmentVariable("POS_PRINTER_DIR");
            Directory.CreateDirectory(folder);
            int copy = 1;
            while (File.Exists(Path.Combine(folder, orderId + "-" + receipt + "-" + copy + ".txt")))
                copy++;
            File.WriteAllText(Path.Combine(folder, orderId + "-" + receipt + "-" + copy + ".txt"), text.ToString());
        }
    }
}
