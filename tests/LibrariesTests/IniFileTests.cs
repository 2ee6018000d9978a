using System;
using System.IO;
using System.Linq;
using Xunit;

public class IniFileTests : IDisposable
{
    readonly string path = Path.Combine(Path.GetTempPath(), "ini" + Guid.NewGuid().ToString("N") + ".ini");

    public void Dispose() { File.Delete(path); }

    IniFile.IniFile Load(string text)
    {
        File.WriteAllText(path, text);
        return new IniFile.IniFile(path, '|', true);
    }

    const string Sample = "stray text\n[Voice]\nIndex=\"3\"\nRate = 2\n=ignored\n\n[Keys] (Custom Section)\n\"a\"|\"b\"|\"c\"\n\"d\"|\"e|f\"\n";

    [Fact]
    public void LoadReadSetRemoveClose()
    {
        var ini = Load(Sample);
        Assert.Equal("3", ini.GetKey("Voice", "Index"));
        Assert.Equal("2", ini.GetKey("Voice", "Rate"));
        var keys = (string[,])ini.GetCustomSection("Keys");
        Assert.Equal("e|f", keys[1, 1]);
        Assert.Equal("c", keys[0, 2]);   // a shorter row after a longer one loses no column
        Assert.Equal(new[] { "Keys", "Voice" }, ini.GetSections().Cast<string>().OrderBy(s => s));
        Assert.Equal(new[] { "Index", "Rate" }, ini.GetKeys("Voice").Cast<string>().OrderBy(s => s));
        Assert.True(ini.ContainsKey("Voice", "Rate"));
        Assert.False(ini.ContainsKey("Voice", "Volume"));
        Assert.True(ini.ContainsSection("Keys"));

        ini.SetKey("Voice", "Index", "4");
        ini.SetKey("Options", "AlwaysSave", "True");
        ini.SetCustomSection("Rows", new string[,] { { "x", "y" } });
        ini.SetKey("Keys", "d", "g");    // a custom section's key is its first column
        ini.SetKey("Keys", "h", "i");
        ini.RemoveKey("Voice", "Rate");
        ini.Close();

        var back = new IniFile.IniFile(path, '|', true);
        Assert.Equal("4", back.GetKey("Voice", "Index"));
        Assert.Equal("True", back.GetKey("Options", "AlwaysSave"));
        Assert.False(back.ContainsKey("Voice", "Rate"));
        Assert.Equal("y", ((string[,])back.GetCustomSection("Rows"))[0, 1]);
        var keysBack = (string[,])back.GetCustomSection("Keys");
        Assert.Equal(new[] { "a", "b", "c", "d", "g", "", "h", "i", "" }, keysBack.Cast<string>());
    }

    [Fact]
    public void EmptyAndMissingCustomSections()
    {
        var ini = Load("[Empty] (Custom Section)\n[Next]\nk=v\n");
        Assert.Equal("v", ini.GetKey("Next", "k"));
        Assert.Equal(0, ini.GetCustomSection("Empty").Length);
        Assert.Null(ini.GetCustomSection("Missing"));
    }

    [Fact]
    public void RemovingWhatIsMissingThrows()
    {
        var ini = Load(Sample);
        Assert.Equal("Key not found.", Assert.Throws<ApplicationException>(() => ini.RemoveKey("Voice", "Nope")).Message);
        Assert.Equal("Section not found.", Assert.Throws<ApplicationException>(() => ini.RemoveSection("Nope")).Message);
        ini.RemoveSection("Keys");
        Assert.False(ini.ContainsSection("Keys"));
    }

    [Fact]
    public void MissingFileGivesEmptyInstanceThatCloseCreates()
    {
        var ini = new IniFile.IniFile(path, ',', true);
        Assert.Empty(ini.GetSections());
        ini.SetKey("General", "UserFile", "a,b");
        ini.Close();
        Assert.Equal("a,b", new IniFile.IniFile(path, ',', true).GetKey("General", "UserFile"));
    }
}
