// Stand-in for ClESNfs.ClCLSS, the network file store client's state of a download: how much of it
// has come (complete_size) of all (total_size).
namespace ClESNfs
{
    public struct ClCLSS
    {
        public long complete_size;
        public long total_size;
    }
}
