// Stand-in for DevExpress.XtraSpellChecker (DevExpress is not served): cManagerCommon only
// declares a field of this type (cManagerSettings.gDictionary).
namespace DevExpress.XtraSpellChecker
{
    public class SpellCheckerOpenOfficeDictionary
    {
    }
}
