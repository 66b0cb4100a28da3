using System;
using VALDEZA.Properties;

// Prints a few of VALDEZA's settings; given an argument, stores it in SYLastLoginDate and saves it for the next run.
class Program
{
    static void Main(string[] args)
    {
        Settings settings = Settings.Default;
        Console.WriteLine("LoginUser: " + settings.LoginUser);
        Console.WriteLine("save: " + settings.save);
        Console.WriteLine("SYLastLoginDate: " + settings.SYLastLoginDate);
        if (args.Length > 0)
        {
            settings.SYLastLoginDate = args[0];
            settings.Save();
            Console.WriteLine("saved SYLastLoginDate: " + args[0]);
        }
    }
}
