using Hashing;
using Xunit;

public class PasswordHasherTests
{
    [Fact]
    public void SaltedHashVerifiesOnlyTheTextItWasMadeFrom()
    {
        string hashed = PasswordHasher.ComputeSaltedHash("secret", null);
        Assert.True(PasswordHasher.VerifyHash("secret", hashed));
        Assert.False(PasswordHasher.VerifyHash("Secret", hashed));
        Assert.False(PasswordHasher.VerifyHash("secret", "not base64!"));
    }
}
