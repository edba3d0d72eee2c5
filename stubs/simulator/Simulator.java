// Stand-in for the outside simulator jar that Começar starts; it is not the real game engine.
// java -jar simulator.jar "<start file>/" "<input folder>/" "<output folder>/"
// Plays a short match of random moves: writes <output>/<t>.0.xml each step, prints "<t+1>.0",
// prints "home goal" or "away goal" when the ball crosses a goal line, and ends with final.xml.
import java.io.File;
import java.io.FileWriter;
import java.io.IOException;
import java.util.ArrayList;
import java.util.List;
import java.util.Random;
import javax.xml.parsers.DocumentBuilderFactory;
import org.w3c.dom.Document;
import org.w3c.dom.Node;

public class Simulator {
    static final int WIDTH = 358, HEIGHT = 493, STEPS = 90;

    public static void main(String[] args) throws Exception {
        Document doc = DocumentBuilderFactory.newInstance().newDocumentBuilder().parse(new File(args[0]));
        // Each team element holds its name, then one element per player.
        List<Node> home = elements(doc.getElementsByTagName("team").item(0));
        List<Node> away = elements(doc.getElementsByTagName("team").item(1));
        int homeCount = elements(home.get(1)).size();
        int awayCount = elements(away.get(1)).size();
        String seed = home.get(0).getTextContent() + away.get(0).getTextContent();
        Random random = new Random(seed.hashCode());
        File output = new File(args[2]);

        int homeGoals = 0, awayGoals = 0;
        int ballX = WIDTH / 2, ballY = HEIGHT / 2;
        for (int t = 0; t < STEPS; t++) {
            ballX = Math.max(0, Math.min(WIDTH, ballX + random.nextInt(61) - 30));
            ballY += random.nextInt(201) - 100;
            if (ballY < 0 || ballY > HEIGHT) {
                // The home team attacks the top goal line, the away team the bottom one.
                if (ballY < 0) {
                    homeGoals++;
                    System.out.println("home goal");
                } else {
                    awayGoals++;
                    System.out.println("away goal");
                }
                ballX = WIDTH / 2;
                ballY = HEIGHT / 2;
            }
            StringBuilder xml = new StringBuilder("<step>");
            xml.append(score(homeGoals, awayGoals));
            xml.append("<ball><id>ball</id>").append(position(ballX, ballY)).append("</ball>");
            xml.append(team("hometeam", 0, homeCount, HEIGHT * 3 / 4, random));
            xml.append(team("awayteam", homeCount, awayCount, HEIGHT / 4, random));
            write(new File(output, t + ".0.xml"), xml.append("</step>").toString());
            System.out.println((t + 1) + ".0");
            System.out.flush();
            Thread.sleep(250);
        }
        write(new File(output, "final.xml"), "<final>" + score(homeGoals, awayGoals) + "</final>");
    }

    // Each player stays a little around its place: spread across its half, in file order.
    static String team(String tag, int firstId, int count, int row, Random random) {
        StringBuilder xml = new StringBuilder("<" + tag + ">");
        for (int i = 0; i < count; i++) {
            int x = WIDTH * (i + 1) / (count + 1) + random.nextInt(21) - 10;
            int y = row + (i % 2) * 40 - 20 + random.nextInt(21) - 10;
            xml.append("<player><id>").append(firstId + i).append("</id>").append(position(x, y)).append("</player>");
        }
        return xml.append("</" + tag + ">").toString();
    }

    static String score(int home, int away) {
        return "<score><home>" + home + "</home><away>" + away + "</away></score>";
    }

    static String position(int x, int y) {
        return "<position><x>" + x + "</x><y>" + y + "</y></position>";
    }

    static List<Node> elements(Node parent) {
        List<Node> result = new ArrayList<>();
        for (Node n = parent.getFirstChild(); n != null; n = n.getNextSibling()) {
            if (n.getNodeType() == Node.ELEMENT_NODE) result.add(n);
        }
        return result;
    }

    static void write(File file, String text) throws IOException {
        try (FileWriter writer = new FileWriter(file)) {
            writer.write(text);
        }
    }
}
