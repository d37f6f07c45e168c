using System;

namespace AutoAnswer
{
    class Program
    {
        static void Main(string[] args)
        {
            var username = "username";
            var password = "password";

            var endpoint = new Endpoint(username, password, "");
            // The optional argument is the port to listen on.
            if (args.Length > 0)
                endpoint.Port = int.Parse(args[0]);
            // Initialize must run before Register.
            endpoint.Initialize();
            endpoint.Register();

            // Blocks the main thread so calls keep being answered until a key is pressed.
            Console.ReadKey();

            endpoint.Shutdown();
        }
    }
}
