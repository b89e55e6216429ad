/*
 * Declares an empty class with no state and only a parameterless constructor.
 */
namespace HelpViewer
{
    public class HelpPlaceholder
    {
        public HelpPlaceholder()
        {
        }
    }
}
