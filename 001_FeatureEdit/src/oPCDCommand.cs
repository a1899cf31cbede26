/*
 * Declares a public class in the FeatureEdit namespace that has no members or behavior.
 */
using PCDLRN;


namespace FeatureEdit
{
    public class oPCDCommand
    {
    }
}
