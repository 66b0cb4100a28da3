using System;
using System.IO;
using VALDEZA.Properties;
using Xunit;

public class SettingsTests
{
    [Fact]
    public void DefaultsComeFromAttributesAndChangesSurviveSaveAndReload()
    {
        // A fresh folder for user.config (read by Mono's settings provider), so every run starts from the defaults.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()));
        Settings settings = Settings.Default;
        Assert.Equal("P3+lCxJxwUM=", settings.user);
        Assert.True(settings.save);

        settings.SYLastLoginDate = "2026-12-15";
        settings.Save();
        settings.Reload();
        Assert.Equal("2026-12-15", settings.SYLastLoginDate);
    }
}
