// Stand-in for ESFpCore.EsFpCore, the fingerprint reader: it gathers a finger from the reader and
// matches it against the templates the server sends. This machine has no reader: the finger placed
// on it is the file that the environment variable ES_FP_READER names, whose text is the finger's
// features (no setting, no file or an empty one: nothing gathered).
using System;
using System.IO;

namespace ESFpCore
{
    public class EsFpCore
    {
        /// <summary>Gathers the finger on the reader; false when nothing is gathered.</summary>
        public bool GatherFpFeatures(string prompt, string title, ref string features, int timeout)
        {
            string file = Environment.GetEnvironmentVariable("ES_FP_READER");
            features = string.IsNullOrEmpty(file) || !File.Exists(file) ? "" : File.ReadAllText(file).Trim();
            return features != "";
        }

        /// <summary>
        /// Gathers a finger and matches it against templates; true with matchedIndex set to the
        /// index of the template equal to the finger's features.
        /// </summary>
        public bool GatherAndMatchFpFeatures(string prompt, string title, string[] templates, ref long matchedIndex, int timeout)
        {
            string features = "";
            matchedIndex = GatherFpFeatures(prompt, title, ref features, timeout) ? Array.IndexOf(templates, features) : -1;
            return matchedIndex >= 0;
        }
    }
}
