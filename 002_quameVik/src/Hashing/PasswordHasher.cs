using System;
using System.Security.Cryptography;
using System.Text;

namespace Hashing
{
    internal class PasswordHasher
    {
        internal static string ComputeSaltedHash(string inputText, byte[] salt)
        {
            //if we have no salt, generate a random salt
            if (salt == null)
            {
                int minSaltSize = 4;
                int maxSaltSize = 8;

                //lets make up a random lenght
                System.Random random = new Random();
                int saltSize = random.Next(minSaltSize, maxSaltSize);

                //generate our salt
                salt = new byte[saltSize];
                RNGCryptoServiceProvider provider = new RNGCryptoServiceProvider();
                provider.GetNonZeroBytes(salt);
            }

            //convert our input to an array of bytes
            byte[] InputInBytes = Encoding.UTF8.GetBytes(inputText);

            //append both of our arrays so we have one hash to be transformed
            byte[] hashBox = new byte[InputInBytes.Length + salt.Length];
            for (int i = 0; i < InputInBytes.Length; i++)
                hashBox[i] = InputInBytes[i];

            for (int i = 0; i < salt.Length; i++)
                hashBox[InputInBytes.Length + i] = salt[i];

            HashAlgorithm hash = new SHA1Managed();
            //get our new hash
            byte[] hashValue = hash.ComputeHash(hashBox);

            byte[] hashWithSalt = new byte[hashValue.Length + salt.Length];

            for (int i = 0; i < hashValue.Length; i++)
                hashWithSalt[i] = hashValue[i];

            for (int i = 0; i < salt.Length; i++)
                hashWithSalt[hashValue.Length + i] = salt[i];

            string hasString = Convert.ToBase64String(hashWithSalt);

            return hasString;

        }

        internal static bool VerifyHash(string inputText, string hashedText)
        {

            if (inputText == "")
                return false;
            else if (hashedText == "") { return false; }


            //SHA1 hashes are 160 bits long, the salt follows the hash
            int hashSizeInBytes = 160 / 8;

            byte[] hashWithSalt;

            try
            {
                hashWithSalt = (byte[])Convert.FromBase64String(hashedText);
            }
            catch (Exception)
            {
                //if the database input is not valid return false
                return false;
            }

            if (hashWithSalt.Length < hashSizeInBytes)
                return false;

            //the salt is everything after the hash
            byte[] salt = new byte[hashWithSalt.Length - hashSizeInBytes];

            //take our salt value bytes from behind the hash
            for (int i = 0; i < salt.Length; i++)
                salt[i] = hashWithSalt[hashSizeInBytes + i];

            string compareHashString = ComputeSaltedHash(inputText, salt);

            if (FixedTimeEquals(hashedText, compareHashString))
                return true;
            else
                return false;

        }

        private static bool FixedTimeEquals(string a, string b)
        {
            if (a == null || b == null)
                return a == b;

            int diff = a.Length ^ b.Length;
            for (int i = 0; i < a.Length && i < b.Length; i++)
                diff |= a[i] ^ b[i];

            return diff == 0;
        }

    }

}
