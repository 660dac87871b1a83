using System.Windows.Forms;
using Xunit;
using static Collection;

public class JobTests
{
    [Fact]
    public void SelectingATuneShowsItsDetails()
    {
        var form = StartForm(MakeCollection());
        var tree = form.Get<TreeView>("HVSCFolderView");
        var h = Find(Find(tree.Nodes, "MUSICIANS (0)").Nodes, "H (0)");
        tree.SelectedNode = Find(h.Nodes, "Huelsbeck_Chris (1)");
        var list = form.Get<TreeView>("SidList");
        Assert.Equal(new[] { "Great_Giana_Sisters.sid" }, new[] { list.Nodes[0].Text });
        list.SelectedNode = list.Nodes[0];
        Assert.StartsWith("Great Giana Sisters", form.Get<TextBox>("lblSidTitle").Text);
        Assert.StartsWith("Chris Huelsbeck", form.Get<TextBox>("lblSidAuthor").Text);
        Assert.Equal("03:12", form.Get<TextBox>("lblSidSongLength").Text);
        form.Close();
    }
}
