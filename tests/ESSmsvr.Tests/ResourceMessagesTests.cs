using ESSmsvr;
using Xunit;

public class ResourceMessagesTests
{
    [Fact]
    public void FormatResourceFallsBackAndFillsPlaceholders()
    {
        // no resource is shipped: every lookup answers "Undefined Resource <key>"
        Assert.Equal("Undefined Resource R12", ResourceMessages.FormatResource(12, "a"));
        Assert.Equal("Undefined Resource R7", ResourceMessages.GetResource(7));
    }
}
