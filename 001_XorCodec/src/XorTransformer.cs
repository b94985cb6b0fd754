/*
 * XORs each UTF-16 char of a string, or each byte of a double, with 123; the same call applied
 * twice restores the input, as Main shows.
 */
using System;
using System.Text;

namespace dorravan
{
    public class eny
    {
        [STAThread]
        static void Main(string[] args)
        {
            double d = 12345.1234567;
            d = encrypt(d);//double型加密
            Console.WriteLine(d);
            d = encrypt(d);//再反解密解密
            Console.WriteLine(d);
            string str = "你好!Hello World";
            str = encrypt(str);
            Console.WriteLine(str);
            str = encrypt(str);
            Console.WriteLine(str);
        }
        //加密算法
        public static string encrypt(string str) 
        {
            char[] n = str.ToCharArray();
            for (int i = 0; i < n.Length; i++)
            {
                // For example, 'H' (72) ^ 123 = 51, which is '3', and 51 ^ 123 gives 72 again.
                int t = n[i] ^ 123;
                n[i] = (char)t;
            }
            return new string(n);
        }
        //double型计算算法
        public static double encrypt(double f)
        {
            byte[] t = BitConverter.GetBytes(f);
            for (int i = 0; i < t.Length; i++)
                t[i] = (byte)(t[i] ^ 123);
            return BitConverter.ToDouble(t, 0);
        }
    }
}
