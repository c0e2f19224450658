// Stand-in: declarations only of the outside COM type libraries that the POS's type library
// (001_BRASARA) names: VBA's Collection, CmUtils' printer types, adRes' language ids and adXml's
// XML object. No member of them is called here, so they hold no members.
namespace VBA
{
    public interface Collection
    {
    }
}

namespace CmUtils
{
    public enum ESmallPrinters
    {
        CMSLIP1 = 0
    }
}

namespace adRes
{
    public enum ELangID
    {
    }
}

namespace adXml
{
    public interface CXML
    {
    }
}
