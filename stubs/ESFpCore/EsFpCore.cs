// Stand-in for ESFpCore.EsFpCore, the fingerprint reader: it gathers a finger from the reader and
// matches it against the templates the server sends. This machine has no reader, so nothing is
// gathered and no template matches.
namespace ESFpCore
{
    public class EsFpCore
    {
        /// <summary>
        /// Gathers a finger and matches it against templates; true with matchedIndex set to the
        /// matching template's index. Without a reader nothing is gathered: false.
        /// </summary>
        public bool GatherAndMatchFpFeatures(string prompt, string title, string[] templates, ref long matchedIndex, int timeout)
        {
            matchedIndex = -1;
            return false;
        }
    }
}
