/*
 * Empty class with only a parameterless constructor and no other members.
 */
namespace Palladium.Views.Business
{
    public class YodleeIntegration
    {
        public YodleeIntegration()
        {
        }
    }
}
