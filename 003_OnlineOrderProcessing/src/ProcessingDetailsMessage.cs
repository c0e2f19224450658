/*
 * Turns an error code into a message text. GetErrorMessageStringTemplate picks a template for the
 * code, and GetActualErrorMessages then fills its positional placeholders from a
 * NameValueCollection. The intermediate text is kept in the errMessTemplate and errActualMess
 * fields, which each call overwrites. Failures are logged through CommonFunctions and rethrown.
 */
using System;
using System.Collections.Specialized;

namespace OnlineOrderProcessing
{
    public class ProcessingDetailsMessage
    {
        CommonFunctions clsCF = new CommonFunctions();
        private string errMessTemplate;
        private string errActualMess;      

        public string ErrorMessages(EnumErrorsMessages ErrorType, NameValueCollection nvc)
        {
            try
            {
                errMessTemplate = "";
                errMessTemplate = GetErrorMessageStringTemplate(ErrorType);
                return GetActualErrorMessages(errMessTemplate, nvc);
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }            
        }


        /// <summary>
        /// Replaces "{i}" with the i-th value of nvc for i from 0 to Count-1, matching by position,
        /// not by key. For code 4001 and one value "7", "General ErrorType Number : {0}" becomes
        /// "General ErrorType Number : 7". If nvc has no non-null keys, the result is "" rather
        /// than the template. Placeholders with no matching value stay in the text.
        /// </summary>
        private string GetActualErrorMessages(string errMessTemplate, NameValueCollection nvc)
        {
            errActualMess = "";
            try
            {
                errActualMess = "";
                if (nvc.HasKeys())
                {
                    for (int i = 0; i < nvc.Count; i++)
                    {
                        errActualMess = nvc.Get(i);
                        errMessTemplate=errMessTemplate.Replace("{" + i + "}", errActualMess);
                    }
                    errActualMess = errMessTemplate;
                }
                return (errActualMess);
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }            
        }

        /// <summary>
        /// Chooses by the enum's hash code, which for an int-based enum equals its number; a code
        /// with no case gives an empty template. The 3001 text marks its slot as #1#, which the {i}
        /// replacement does not touch, and the x002 codes return just their number as text.
        /// </summary>
        private string GetErrorMessageStringTemplate(EnumErrorsMessages ErrorType)
        {
            try
            {
                string strETemp = "";
                switch (ErrorType.GetHashCode())
                {
                    case 1001: //MenuItemIdNotFound
                        strETemp = "No Corrosponding Aldelo's MenuItem ID found for selraRo MenuItem ID {0}";
                        break;

                    case 1002:
                        strETemp = "1002";
                        break;

                    case 2001:
                        strETemp = "No Corrosponding Aldelo's MenuModifier ID found for selraRo MenuAddOnOption ID {0}";
                        break;

                    case 2002:
                        strETemp = "2002";
                        break;

                    case 3001:
                        strETemp = "No Proper Credit Card Info found for #1#";
                        break;

                    case 3002:
                        strETemp = "3002";
                        break;

                    case 4001:
                        strETemp = "General ErrorType Number : {0}";
                        break;

                    case 4002:
                        strETemp = "4002";
                        break;

                }
                return (strETemp);
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }            
        }
    }
}
