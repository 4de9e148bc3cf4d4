// Stand-in for SpireHelper.SpireHelper, the helper around the licensed Spire.XLS library. No Spire
// licence key is bound here, so the add-in exports through Excel itself.
namespace SpireHelper
{
    public static class SpireHelper
    {
        /// <summary>Whether a Spire licence key is bound: none is.</summary>
        public static bool HasBindKey { get { return false; } }
    }
}
