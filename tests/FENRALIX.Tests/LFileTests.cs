/*
 * xUnit tests that each copy a shipped licence file to a temp file and open it with the trial and
 * last-used-time options on. They cover the first open, a changed byte, a turned-back clock, saved
 * values, the disabled mode and refused codes. Opening the same path again loads what the earlier
 * instance saved.
 */
using System;
using System.IO;
using FENRALIX;
using Xunit;

public class LFileTests
{
    // Each test works on its own copy of the shipped trial file.
    static string Copy()
    {
        // A new GUID name keeps each test's file separate from the others.
        string p = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".lf");
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SpeechTags.lf"), p);
        return p;
    }

    static LFile Open(string p)
    {
        // The initializer order matters here, because assigning LFName opens the file using the
        // password and options set before it.
        return new LFile { EZTrial = true, UseLastUsedTime = true, LFPassword = "LICENSE_FILE_PASSWORD", LFName = p };
    }

    [Fact]
    public void FirstOpenStartsThirtyDayTrial()
    {
        var f = Open(Copy());
        Assert.True(f.IsLFOpen);
        Assert.True(f.IsDemo);
        Assert.False(f.IsExpired);
        // This relies on the shipped file having 30 trial days and no hard date yet.
        Assert.Equal(30, f.DaysLeft);
    }

    [Fact]
    public void ChangedByteDoesNotOpen()
    {
        string p = Copy();
        byte[] b = File.ReadAllBytes(p);
        // Flipping the low bit of one byte means the hashed text no longer matches the stored
        // hash.
        b[10] ^= 1;
        File.WriteAllBytes(p, b);
        Assert.False(Open(p).IsLFOpen);
    }

    [Fact]
    public void FutureLastUsedTimeIsClockTurnedBack()
    {
        string p = Copy();
        // Tomorrow's date, combined with the time just stored, is later than now on the next open.
        Open(p).SetVarDate(SKGETVARDATE.SK_VAR_LAST_DATE, DateTime.Today.AddDays(1));
        Assert.True(Open(p).IsClockTurnedBack);
    }

    [Fact]
    public void SetVarNumPersists()
    {
        string p = Copy();
        Open(p).SetVarNum(SKGETVARNUM.SK_VAR_UDEF_NUM_1, 42);
        Assert.Equal(42, Open(p).GetVarNum(SKGETVARNUM.SK_VAR_UDEF_NUM_1));
    }

    [Fact]
    public void DisabledIsExpired()
    {
        string p = Copy();
        // The setter saves at once, so a new instance reads "D".
        Open(p).ExpireMode = "D";
        Assert.True(Open(p).IsExpired);
    }

    [Fact]
    public void MadeUpCodesAreRefused()
    {
        var f = Open(Copy());
        // The session code and computer number are correct, so only the code check can refuse.
        Assert.NotEqual(31, f.TCode(12345, 67890, f.TCSessionCode, f.CPCompNo, 0));
        Assert.Equal("E", f.ExpireMode);
        Assert.True(f.IsDemo);
    }
}
