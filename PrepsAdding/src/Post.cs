/*
 * Pairs an integer Id with a float Norm, both set by the constructor.
 */
namespace PrepsAdding
{
    public class Post
    {
        public int Id { get; set; }
        public float Norm { get; set; }
        public Post(int id, float norm)
        {
            Id = id;
            Norm = norm;
        }
    }
}
